<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterEnergyEditor
    Inherits Basler.IXSATRO.ScreenLibrary.BaseEditForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterEnergyEditor))
        Me.uiVAHoursTotal = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTotalVarGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiNegVarTotal = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPosVarTotal = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTotalWattGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiNegWattTotal = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPosWattTotal = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiTotalVarGroup.SuspendLayout()
        Me.uiTotalWattGroup.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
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
        Me.uiToolTipController.Appearance.Image = CType(resources.GetObject("uiToolTipController.Appearance.Image"), System.Drawing.Image)
        Me.uiToolTipController.Appearance.Options.UseBackColor = True
        Me.uiToolTipController.Appearance.Options.UseBorderColor = True
        Me.uiToolTipController.Appearance.Options.UseFont = True
        Me.uiToolTipController.Appearance.Options.UseForeColor = True
        Me.uiToolTipController.AppearanceTitle.Font = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Font"), System.Drawing.Font)
        Me.uiToolTipController.AppearanceTitle.ForeColor = CType(resources.GetObject("uiToolTipController.AppearanceTitle.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.AppearanceTitle.GradientMode = CType(resources.GetObject("uiToolTipController.AppearanceTitle.GradientMode"), System.Drawing.Drawing2D.LinearGradientMode)
        Me.uiToolTipController.AppearanceTitle.Image = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Image"), System.Drawing.Image)
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'uiVAHoursTotal
        '
        resources.ApplyResources(Me.uiVAHoursTotal, "uiVAHoursTotal")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiVAHoursTotal, CType(resources.GetObject("uiVAHoursTotal.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiVAHoursTotal.AllowUpDownArrows = True
        Me.uiVAHoursTotal.DeviceData = Nothing
        Me.uiVAHoursTotal.DeviceFormat = Nothing
        Me.uiVAHoursTotal.DeviceNumIncrement = Nothing
        Me.uiVAHoursTotal.DeviceNumMax = Nothing
        Me.uiVAHoursTotal.DeviceNumMin = Nothing
        Me.uiVAHoursTotal.DeviceNumZeroAllowed = False
        Me.uiVAHoursTotal.IgnoreDeviceAndSettingsRead = False
        Me.uiVAHoursTotal.IsValidObject = False
        Me.uiVAHoursTotal.Name = "uiVAHoursTotal"
        Me.uiVAHoursTotal.TextBoxReadOnly = False
        Me.uiVAHoursTotal.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiVAHoursTotal.TextBoxSize = New System.Drawing.Size(160, 20)
        Me.uiToolTipController.SetTitle(Me.uiVAHoursTotal, resources.GetString("uiVAHoursTotal.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiVAHoursTotal, resources.GetString("uiVAHoursTotal.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiVAHoursTotal, CType(resources.GetObject("uiVAHoursTotal.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiVAHoursTotal.Unit = Nothing
        '
        'uiTotalVarGroup
        '
        resources.ApplyResources(Me.uiTotalVarGroup, "uiTotalVarGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiTotalVarGroup, CType(resources.GetObject("uiTotalVarGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiTotalVarGroup.Controls.Add(Me.uiNegVarTotal)
        Me.uiTotalVarGroup.Controls.Add(Me.uiPosVarTotal)
        Me.uiTotalVarGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTotalVarGroup.Name = "uiTotalVarGroup"
        Me.uiTotalVarGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiTotalVarGroup, resources.GetString("uiTotalVarGroup.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiTotalVarGroup, resources.GetString("uiTotalVarGroup.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiTotalVarGroup, CType(resources.GetObject("uiTotalVarGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiNegVarTotal
        '
        resources.ApplyResources(Me.uiNegVarTotal, "uiNegVarTotal")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiNegVarTotal, CType(resources.GetObject("uiNegVarTotal.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiNegVarTotal.AllowUpDownArrows = True
        Me.uiNegVarTotal.DeviceData = Nothing
        Me.uiNegVarTotal.DeviceFormat = Nothing
        Me.uiNegVarTotal.DeviceNumIncrement = Nothing
        Me.uiNegVarTotal.DeviceNumMax = Nothing
        Me.uiNegVarTotal.DeviceNumMin = Nothing
        Me.uiNegVarTotal.DeviceNumZeroAllowed = False
        Me.uiNegVarTotal.IgnoreDeviceAndSettingsRead = False
        Me.uiNegVarTotal.IsValidObject = False
        Me.uiNegVarTotal.Name = "uiNegVarTotal"
        Me.uiNegVarTotal.TextBoxReadOnly = False
        Me.uiNegVarTotal.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNegVarTotal.TextBoxSize = New System.Drawing.Size(160, 20)
        Me.uiToolTipController.SetTitle(Me.uiNegVarTotal, resources.GetString("uiNegVarTotal.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiNegVarTotal, resources.GetString("uiNegVarTotal.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiNegVarTotal, CType(resources.GetObject("uiNegVarTotal.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiNegVarTotal.Unit = Nothing
        '
        'uiPosVarTotal
        '
        resources.ApplyResources(Me.uiPosVarTotal, "uiPosVarTotal")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiPosVarTotal, CType(resources.GetObject("uiPosVarTotal.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiPosVarTotal.AllowUpDownArrows = True
        Me.uiPosVarTotal.DeviceData = Nothing
        Me.uiPosVarTotal.DeviceFormat = Nothing
        Me.uiPosVarTotal.DeviceNumIncrement = Nothing
        Me.uiPosVarTotal.DeviceNumMax = Nothing
        Me.uiPosVarTotal.DeviceNumMin = Nothing
        Me.uiPosVarTotal.DeviceNumZeroAllowed = False
        Me.uiPosVarTotal.IgnoreDeviceAndSettingsRead = False
        Me.uiPosVarTotal.IsValidObject = False
        Me.uiPosVarTotal.Name = "uiPosVarTotal"
        Me.uiPosVarTotal.TextBoxReadOnly = False
        Me.uiPosVarTotal.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPosVarTotal.TextBoxSize = New System.Drawing.Size(160, 20)
        Me.uiToolTipController.SetTitle(Me.uiPosVarTotal, resources.GetString("uiPosVarTotal.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiPosVarTotal, resources.GetString("uiPosVarTotal.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiPosVarTotal, CType(resources.GetObject("uiPosVarTotal.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiPosVarTotal.Unit = Nothing
        '
        'uiTotalWattGroup
        '
        resources.ApplyResources(Me.uiTotalWattGroup, "uiTotalWattGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiTotalWattGroup, CType(resources.GetObject("uiTotalWattGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiTotalWattGroup.Controls.Add(Me.uiNegWattTotal)
        Me.uiTotalWattGroup.Controls.Add(Me.uiPosWattTotal)
        Me.uiTotalWattGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTotalWattGroup.Name = "uiTotalWattGroup"
        Me.uiTotalWattGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiTotalWattGroup, resources.GetString("uiTotalWattGroup.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiTotalWattGroup, resources.GetString("uiTotalWattGroup.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiTotalWattGroup, CType(resources.GetObject("uiTotalWattGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiNegWattTotal
        '
        resources.ApplyResources(Me.uiNegWattTotal, "uiNegWattTotal")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiNegWattTotal, CType(resources.GetObject("uiNegWattTotal.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiNegWattTotal.AllowUpDownArrows = True
        Me.uiNegWattTotal.DeviceData = Nothing
        Me.uiNegWattTotal.DeviceFormat = Nothing
        Me.uiNegWattTotal.DeviceNumIncrement = Nothing
        Me.uiNegWattTotal.DeviceNumMax = Nothing
        Me.uiNegWattTotal.DeviceNumMin = Nothing
        Me.uiNegWattTotal.DeviceNumZeroAllowed = False
        Me.uiNegWattTotal.IgnoreDeviceAndSettingsRead = False
        Me.uiNegWattTotal.IsValidObject = False
        Me.uiNegWattTotal.Name = "uiNegWattTotal"
        Me.uiNegWattTotal.TextBoxReadOnly = False
        Me.uiNegWattTotal.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNegWattTotal.TextBoxSize = New System.Drawing.Size(160, 20)
        Me.uiToolTipController.SetTitle(Me.uiNegWattTotal, resources.GetString("uiNegWattTotal.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiNegWattTotal, resources.GetString("uiNegWattTotal.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiNegWattTotal, CType(resources.GetObject("uiNegWattTotal.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiNegWattTotal.Unit = Nothing
        '
        'uiPosWattTotal
        '
        resources.ApplyResources(Me.uiPosWattTotal, "uiPosWattTotal")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiPosWattTotal, CType(resources.GetObject("uiPosWattTotal.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiPosWattTotal.AllowUpDownArrows = True
        Me.uiPosWattTotal.DeviceData = Nothing
        Me.uiPosWattTotal.DeviceFormat = Nothing
        Me.uiPosWattTotal.DeviceNumIncrement = Nothing
        Me.uiPosWattTotal.DeviceNumMax = Nothing
        Me.uiPosWattTotal.DeviceNumMin = Nothing
        Me.uiPosWattTotal.DeviceNumZeroAllowed = False
        Me.uiPosWattTotal.IgnoreDeviceAndSettingsRead = False
        Me.uiPosWattTotal.IsValidObject = False
        Me.uiPosWattTotal.Name = "uiPosWattTotal"
        Me.uiPosWattTotal.TextBoxReadOnly = False
        Me.uiPosWattTotal.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPosWattTotal.TextBoxSize = New System.Drawing.Size(160, 20)
        Me.uiToolTipController.SetTitle(Me.uiPosWattTotal, resources.GetString("uiPosWattTotal.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiPosWattTotal, resources.GetString("uiPosWattTotal.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiPosWattTotal, CType(resources.GetObject("uiPosWattTotal.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiPosWattTotal.Unit = Nothing
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.uiToolTipController.SetAllowHtmlText(Me.FlowLayoutPanel1, CType(resources.GetObject("FlowLayoutPanel1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.FlowLayoutPanel1.Controls.Add(Me.uiTotalWattGroup)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiTotalVarGroup)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiVAHoursTotal)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.uiToolTipController.SetTitle(Me.FlowLayoutPanel1, resources.GetString("FlowLayoutPanel1.Title"))
        Me.uiToolTipController.SetToolTip(Me.FlowLayoutPanel1, resources.GetString("FlowLayoutPanel1.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.FlowLayoutPanel1, CType(resources.GetObject("FlowLayoutPanel1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'MeterEnergyEditor
        '
        resources.ApplyResources(Me, "$this")
        Me.uiToolTipController.SetAllowHtmlText(Me, CType(resources.GetObject("$this.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "MeterEnergyEditor"
        Me.TabText = "MeterEnergyEditor"
        Me.uiToolTipController.SetTitle(Me, resources.GetString("$this.Title"))
        Me.uiToolTipController.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me, CType(resources.GetObject("$this.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.Controls.SetChildIndex(Me.FlowLayoutPanel1, 0)
        Me.uiTotalVarGroup.ResumeLayout(False)
        Me.uiTotalWattGroup.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiTotalWattGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiPosWattTotal As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiNegWattTotal As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTotalVarGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiNegVarTotal As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPosVarTotal As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiVAHoursTotal As CustomControls.NumericTextBoxAndLabel
    Private WithEvents FlowLayoutPanel1 As FlowLayoutPanel
End Class
