<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _55View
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_55View))
        Me.BaslerEnhancedGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiTimeDelay = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiMode = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiLead = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiLag = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiGraph = New Basler.IXSATRO.CustomControls.BaslerZedGraphControl()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.uiLegend1 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.uiLegend2 = New System.Windows.Forms.Label()
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.BaslerGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.BaslerEnhancedGroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.BaslerGroupBox1.SuspendLayout()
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
        'BaslerEnhancedGroupBox1
        '
        Me.BaslerEnhancedGroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.BaslerEnhancedGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerEnhancedGroupBox1, "BaslerEnhancedGroupBox1")
        Me.BaslerEnhancedGroupBox1.Name = "BaslerEnhancedGroupBox1"
        Me.BaslerEnhancedGroupBox1.TabStop = False
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.uiTimeDelay, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.uiMode, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.uiLead, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.uiLag, 0, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'uiTimeDelay
        '
        Me.uiTimeDelay.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTimeDelay, "uiTimeDelay")
        Me.uiTimeDelay.DeviceData = Nothing
        Me.uiTimeDelay.DeviceFormat = Nothing
        Me.uiTimeDelay.DeviceNumIncrement = Nothing
        Me.uiTimeDelay.DeviceNumMax = Nothing
        Me.uiTimeDelay.DeviceNumMin = Nothing
        Me.uiTimeDelay.DeviceNumZeroAllowed = False
        Me.uiTimeDelay.HideUnit = False
        Me.uiTimeDelay.IgnoreDeviceAndSettingsRead = False
        Me.uiTimeDelay.IsValidObject = False
        Me.uiTimeDelay.Name = "uiTimeDelay"
        Me.uiTimeDelay.SpecialAltDisplayUnit = Nothing
        Me.uiTimeDelay.SpecialDisplayUnit = Nothing
        Me.uiTimeDelay.TextBoxReadOnly = False
        Me.uiTimeDelay.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTimeDelay.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiTimeDelay.Unit = ""
        Me.uiTimeDelay.UnitFormat = Nothing
        Me.uiTimeDelay.UseSpecialDisplayUnit = False
        '
        'uiMode
        '
        Me.uiMode.AutoResize = True
        Me.uiMode.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiMode.ComboBoxMinWidth = 100
        Me.uiMode.ComboBoxSize = New System.Drawing.Size(120, 21)
        resources.ApplyResources(Me.uiMode, "uiMode")
        Me.uiMode.DisabledWhileUpdatingDevice = False
        Me.uiMode.Name = "uiMode"
        Me.uiMode.OldState = 0
        Me.uiMode.SelectedIndex = -1
        Me.uiMode.SelectedItem = Nothing
        Me.uiMode.Tag1 = Nothing
        '
        'uiLead
        '
        Me.uiLead.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiLead, "uiLead")
        Me.uiLead.DeviceData = Nothing
        Me.uiLead.DeviceFormat = Nothing
        Me.uiLead.DeviceNumIncrement = Nothing
        Me.uiLead.DeviceNumMax = Nothing
        Me.uiLead.DeviceNumMin = Nothing
        Me.uiLead.DeviceNumZeroAllowed = False
        Me.uiLead.HideUnit = False
        Me.uiLead.IgnoreDeviceAndSettingsRead = False
        Me.uiLead.IsValidObject = False
        Me.uiLead.Name = "uiLead"
        Me.uiLead.SpecialAltDisplayUnit = Nothing
        Me.uiLead.SpecialDisplayUnit = Nothing
        Me.uiLead.TextBoxReadOnly = False
        Me.uiLead.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiLead.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiLead.Unit = ""
        Me.uiLead.UnitFormat = Nothing
        Me.uiLead.UseSpecialDisplayUnit = False
        '
        'uiLag
        '
        Me.uiLag.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiLag, "uiLag")
        Me.uiLag.DeviceData = Nothing
        Me.uiLag.DeviceFormat = Nothing
        Me.uiLag.DeviceNumIncrement = Nothing
        Me.uiLag.DeviceNumMax = Nothing
        Me.uiLag.DeviceNumMin = Nothing
        Me.uiLag.DeviceNumZeroAllowed = False
        Me.uiLag.HideUnit = False
        Me.uiLag.IgnoreDeviceAndSettingsRead = False
        Me.uiLag.IsValidObject = False
        Me.uiLag.Name = "uiLag"
        Me.uiLag.SpecialAltDisplayUnit = Nothing
        Me.uiLag.SpecialDisplayUnit = Nothing
        Me.uiLag.TextBoxReadOnly = False
        Me.uiLag.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiLag.TextBoxSize = New System.Drawing.Size(100, 20)
        Me.uiLag.Unit = ""
        Me.uiLag.UnitFormat = Nothing
        Me.uiLag.UseSpecialDisplayUnit = False
        '
        'uiGraph
        '
        resources.ApplyResources(Me.uiGraph, "uiGraph")
        Me.uiGraph.IsEnableHPan = False
        Me.uiGraph.IsEnableHZoom = False
        Me.uiGraph.IsEnableVPan = False
        Me.uiGraph.IsEnableVZoom = False
        Me.uiGraph.IsShowContextMenu = False
        Me.uiGraph.Name = "uiGraph"
        Me.uiGraph.ScrollGrace = 0.0R
        Me.uiGraph.ScrollMaxX = 0.0R
        Me.uiGraph.ScrollMaxY = 0.0R
        Me.uiGraph.ScrollMaxY2 = 0.0R
        Me.uiGraph.ScrollMinX = 0.0R
        Me.uiGraph.ScrollMinY = 0.0R
        Me.uiGraph.ScrollMinY2 = 0.0R
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiLegend1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiLegend2, 3, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightSteelBlue
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'uiLegend1
        '
        resources.ApplyResources(Me.uiLegend1, "uiLegend1")
        Me.uiLegend1.Name = "uiLegend1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'uiLegend2
        '
        resources.ApplyResources(Me.uiLegend2, "uiLegend2")
        Me.uiLegend2.Name = "uiLegend2"
        '
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.Name = "uiTitle"
        '
        'BaslerGroupBox1
        '
        Me.BaslerGroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.BaslerGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerGroupBox1, "BaslerGroupBox1")
        Me.BaslerGroupBox1.Name = "BaslerGroupBox1"
        Me.BaslerGroupBox1.TabStop = False
        '
        '_55View
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.BaslerGroupBox1)
        Me.Controls.Add(Me.uiTitle)
        Me.Controls.Add(Me.uiGraph)
        Me.Controls.Add(Me.BaslerEnhancedGroupBox1)
        Me.Name = "_55View"
        Me.BaslerEnhancedGroupBox1.ResumeLayout(False)
        Me.BaslerEnhancedGroupBox1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.BaslerGroupBox1.ResumeLayout(False)
        Me.BaslerGroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BaslerEnhancedGroupBox1 As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiMode As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiGraph As Basler.IXSATRO.CustomControls.BaslerZedGraphControl
    Friend WithEvents uiTimeDelay As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiLead As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiLag As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiLegend2 As System.Windows.Forms.Label
    Friend WithEvents uiLegend1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BaslerGroupBox1 As Basler.IXSATRO.CustomControls.BaslerGroupBox

End Class
