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
		Me.BaslerResizingGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
		Me.uiTotalVarGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
		Me.uiNegVarTotal = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
		Me.uiPosVarTotal = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
		Me.uiTotalWattGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
		Me.uiNegWattTotal = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
		Me.uiPosWattTotal = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
		Me.BaslerResizingGroupBox1.SuspendLayout()
		Me.uiTotalVarGroup.SuspendLayout()
		Me.uiTotalWattGroup.SuspendLayout()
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
		'BaslerResizingGroupBox1
		'
		Me.BaslerResizingGroupBox1.Controls.Add(Me.uiTotalVarGroup)
		Me.BaslerResizingGroupBox1.Controls.Add(Me.uiTotalWattGroup)
		Me.BaslerResizingGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
		resources.ApplyResources(Me.BaslerResizingGroupBox1, "BaslerResizingGroupBox1")
		Me.BaslerResizingGroupBox1.Name = "BaslerResizingGroupBox1"
		Me.BaslerResizingGroupBox1.TabStop = False
		'
		'uiTotalVarGroup
		'
		Me.uiTotalVarGroup.Controls.Add(Me.uiNegVarTotal)
		Me.uiTotalVarGroup.Controls.Add(Me.uiPosVarTotal)
		Me.uiTotalVarGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
		resources.ApplyResources(Me.uiTotalVarGroup, "uiTotalVarGroup")
		Me.uiTotalVarGroup.Name = "uiTotalVarGroup"
		Me.uiTotalVarGroup.TabStop = False
		'
		'uiNegVarTotal
		'
		Me.uiNegVarTotal.AllowUpDownArrows = True
		resources.ApplyResources(Me.uiNegVarTotal, "uiNegVarTotal")
		Me.uiNegVarTotal.DeviceData = Nothing
		Me.uiNegVarTotal.DeviceFormat = Nothing
		Me.uiNegVarTotal.DeviceNumIncrement = Nothing
		Me.uiNegVarTotal.DeviceNumMax = Nothing
		Me.uiNegVarTotal.DeviceNumMin = Nothing
		Me.uiNegVarTotal.DeviceNumZeroAllowed = False
		Me.uiNegVarTotal.IgnoreDeviceAndSettingsRead = False
		Me.uiNegVarTotal.IsValidObject = False
		Me.uiNegVarTotal.Name = "uiNegVarTotal"
		Me.uiNegVarTotal.SpecialAltDisplayUnit = Nothing
		Me.uiNegVarTotal.SpecialDisplayUnit = Nothing
		Me.uiNegVarTotal.TextBoxReadOnly = False
		Me.uiNegVarTotal.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
		Me.uiNegVarTotal.TextBoxSize = New System.Drawing.Size(160, 20)
		Me.uiNegVarTotal.Unit = Nothing
		Me.uiNegVarTotal.UseSpecialDisplayUnit = False
		'
		'uiPosVarTotal
		'
		Me.uiPosVarTotal.AllowUpDownArrows = True
		resources.ApplyResources(Me.uiPosVarTotal, "uiPosVarTotal")
		Me.uiPosVarTotal.DeviceData = Nothing
		Me.uiPosVarTotal.DeviceFormat = Nothing
		Me.uiPosVarTotal.DeviceNumIncrement = Nothing
		Me.uiPosVarTotal.DeviceNumMax = Nothing
		Me.uiPosVarTotal.DeviceNumMin = Nothing
		Me.uiPosVarTotal.DeviceNumZeroAllowed = False
		Me.uiPosVarTotal.IgnoreDeviceAndSettingsRead = False
		Me.uiPosVarTotal.IsValidObject = False
		Me.uiPosVarTotal.Name = "uiPosVarTotal"
		Me.uiPosVarTotal.SpecialAltDisplayUnit = Nothing
		Me.uiPosVarTotal.SpecialDisplayUnit = Nothing
		Me.uiPosVarTotal.TextBoxReadOnly = False
		Me.uiPosVarTotal.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
		Me.uiPosVarTotal.TextBoxSize = New System.Drawing.Size(160, 20)
		Me.uiPosVarTotal.Unit = Nothing
		Me.uiPosVarTotal.UseSpecialDisplayUnit = False
		'
		'uiTotalWattGroup
		'
		Me.uiTotalWattGroup.Controls.Add(Me.uiNegWattTotal)
		Me.uiTotalWattGroup.Controls.Add(Me.uiPosWattTotal)
		Me.uiTotalWattGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
		resources.ApplyResources(Me.uiTotalWattGroup, "uiTotalWattGroup")
		Me.uiTotalWattGroup.Name = "uiTotalWattGroup"
		Me.uiTotalWattGroup.TabStop = False
		'
		'uiNegWattTotal
		'
		Me.uiNegWattTotal.AllowUpDownArrows = True
		resources.ApplyResources(Me.uiNegWattTotal, "uiNegWattTotal")
		Me.uiNegWattTotal.DeviceData = Nothing
		Me.uiNegWattTotal.DeviceFormat = Nothing
		Me.uiNegWattTotal.DeviceNumIncrement = Nothing
		Me.uiNegWattTotal.DeviceNumMax = Nothing
		Me.uiNegWattTotal.DeviceNumMin = Nothing
		Me.uiNegWattTotal.DeviceNumZeroAllowed = False
		Me.uiNegWattTotal.IgnoreDeviceAndSettingsRead = False
		Me.uiNegWattTotal.IsValidObject = False
		Me.uiNegWattTotal.Name = "uiNegWattTotal"
		Me.uiNegWattTotal.SpecialAltDisplayUnit = Nothing
		Me.uiNegWattTotal.SpecialDisplayUnit = Nothing
		Me.uiNegWattTotal.TextBoxReadOnly = False
		Me.uiNegWattTotal.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
		Me.uiNegWattTotal.TextBoxSize = New System.Drawing.Size(160, 20)
		Me.uiNegWattTotal.Unit = Nothing
		Me.uiNegWattTotal.UseSpecialDisplayUnit = False
		'
		'uiPosWattTotal
		'
		Me.uiPosWattTotal.AllowUpDownArrows = True
		resources.ApplyResources(Me.uiPosWattTotal, "uiPosWattTotal")
		Me.uiPosWattTotal.DeviceData = Nothing
		Me.uiPosWattTotal.DeviceFormat = Nothing
		Me.uiPosWattTotal.DeviceNumIncrement = Nothing
		Me.uiPosWattTotal.DeviceNumMax = Nothing
		Me.uiPosWattTotal.DeviceNumMin = Nothing
		Me.uiPosWattTotal.DeviceNumZeroAllowed = False
		Me.uiPosWattTotal.IgnoreDeviceAndSettingsRead = False
		Me.uiPosWattTotal.IsValidObject = False
		Me.uiPosWattTotal.Name = "uiPosWattTotal"
		Me.uiPosWattTotal.SpecialAltDisplayUnit = Nothing
		Me.uiPosWattTotal.SpecialDisplayUnit = Nothing
		Me.uiPosWattTotal.TextBoxReadOnly = False
		Me.uiPosWattTotal.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
		Me.uiPosWattTotal.TextBoxSize = New System.Drawing.Size(160, 20)
		Me.uiPosWattTotal.Unit = Nothing
		Me.uiPosWattTotal.UseSpecialDisplayUnit = False
		'
		'MeterEnergyEditor
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.BaslerResizingGroupBox1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Name = "MeterEnergyEditor"
		Me.TabText = "MeterEnergyEditor"
		Me.Controls.SetChildIndex(Me.BaslerResizingGroupBox1, 0)
		Me.BaslerResizingGroupBox1.ResumeLayout(False)
		Me.uiTotalVarGroup.ResumeLayout(False)
		Me.uiTotalWattGroup.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents BaslerResizingGroupBox1 As Basler.IXSATRO.CustomControls.BaslerGroupBox
	Friend WithEvents uiTotalWattGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
	Friend WithEvents uiPosWattTotal As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
	Friend WithEvents uiNegWattTotal As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
	Friend WithEvents uiTotalVarGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
	Friend WithEvents uiNegVarTotal As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
	Friend WithEvents uiPosVarTotal As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel

End Class
