<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DemandWattEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DemandWattEditor))
        Me.BaslerResizingGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiPhaseC = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPhaseB = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTotal = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiPhaseA = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.BaslerResizingGroupBox2 = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiNegTotal = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiNegPhaseB = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiNegPhaseC = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiNegPhaseA = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.BaslerResizingGroupBox1.SuspendLayout()
        Me.BaslerResizingGroupBox2.SuspendLayout()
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
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiPhaseC)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiPhaseB)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiTotal)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiPhaseA)
        Me.BaslerResizingGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerResizingGroupBox1, "BaslerResizingGroupBox1")
        Me.BaslerResizingGroupBox1.Name = "BaslerResizingGroupBox1"
        Me.BaslerResizingGroupBox1.TabStop = False
        '
        'uiPhaseC
        '
        Me.uiPhaseC.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiPhaseC, "uiPhaseC")
        Me.uiPhaseC.DeviceData = Nothing
        Me.uiPhaseC.DeviceFormat = Nothing
        Me.uiPhaseC.DeviceNumIncrement = Nothing
        Me.uiPhaseC.DeviceNumMax = Nothing
        Me.uiPhaseC.DeviceNumMin = Nothing
        Me.uiPhaseC.DeviceNumZeroAllowed = False
        Me.uiPhaseC.IgnoreDeviceAndSettingsRead = False
        Me.uiPhaseC.IsValidObject = False
        Me.uiPhaseC.Name = "uiPhaseC"
        Me.uiPhaseC.SpecialAltDisplayUnit = Nothing
        Me.uiPhaseC.SpecialDisplayUnit = Nothing
        Me.uiPhaseC.TextBoxReadOnly = False
        Me.uiPhaseC.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPhaseC.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiPhaseC.Unit = Nothing
        Me.uiPhaseC.UseSpecialDisplayUnit = False
        '
        'uiPhaseB
        '
        Me.uiPhaseB.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiPhaseB, "uiPhaseB")
        Me.uiPhaseB.DeviceData = Nothing
        Me.uiPhaseB.DeviceFormat = Nothing
        Me.uiPhaseB.DeviceNumIncrement = Nothing
        Me.uiPhaseB.DeviceNumMax = Nothing
        Me.uiPhaseB.DeviceNumMin = Nothing
        Me.uiPhaseB.DeviceNumZeroAllowed = False
        Me.uiPhaseB.IgnoreDeviceAndSettingsRead = False
        Me.uiPhaseB.IsValidObject = False
        Me.uiPhaseB.Name = "uiPhaseB"
        Me.uiPhaseB.SpecialAltDisplayUnit = Nothing
        Me.uiPhaseB.SpecialDisplayUnit = Nothing
        Me.uiPhaseB.TextBoxReadOnly = False
        Me.uiPhaseB.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPhaseB.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiPhaseB.Unit = Nothing
        Me.uiPhaseB.UseSpecialDisplayUnit = False
        '
        'uiTotal
        '
        Me.uiTotal.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiTotal, "uiTotal")
        Me.uiTotal.DeviceData = Nothing
        Me.uiTotal.DeviceFormat = Nothing
        Me.uiTotal.DeviceNumIncrement = Nothing
        Me.uiTotal.DeviceNumMax = Nothing
        Me.uiTotal.DeviceNumMin = Nothing
        Me.uiTotal.DeviceNumZeroAllowed = False
        Me.uiTotal.IgnoreDeviceAndSettingsRead = False
        Me.uiTotal.IsValidObject = False
        Me.uiTotal.Name = "uiTotal"
        Me.uiTotal.SpecialAltDisplayUnit = Nothing
        Me.uiTotal.SpecialDisplayUnit = Nothing
        Me.uiTotal.TextBoxReadOnly = False
        Me.uiTotal.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTotal.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiTotal.Unit = Nothing
        Me.uiTotal.UseSpecialDisplayUnit = False
        '
        'uiPhaseA
        '
        Me.uiPhaseA.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiPhaseA, "uiPhaseA")
        Me.uiPhaseA.DeviceData = Nothing
        Me.uiPhaseA.DeviceFormat = Nothing
        Me.uiPhaseA.DeviceNumIncrement = Nothing
        Me.uiPhaseA.DeviceNumMax = Nothing
        Me.uiPhaseA.DeviceNumMin = Nothing
        Me.uiPhaseA.DeviceNumZeroAllowed = False
        Me.uiPhaseA.IgnoreDeviceAndSettingsRead = False
        Me.uiPhaseA.IsValidObject = False
        Me.uiPhaseA.Name = "uiPhaseA"
        Me.uiPhaseA.SpecialAltDisplayUnit = Nothing
        Me.uiPhaseA.SpecialDisplayUnit = Nothing
        Me.uiPhaseA.TextBoxReadOnly = False
        Me.uiPhaseA.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiPhaseA.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiPhaseA.Unit = Nothing
        Me.uiPhaseA.UseSpecialDisplayUnit = False
        '
        'BaslerResizingGroupBox2
        '
        Me.BaslerResizingGroupBox2.Controls.Add(Me.uiNegTotal)
        Me.BaslerResizingGroupBox2.Controls.Add(Me.uiNegPhaseB)
        Me.BaslerResizingGroupBox2.Controls.Add(Me.uiNegPhaseC)
        Me.BaslerResizingGroupBox2.Controls.Add(Me.uiNegPhaseA)
        Me.BaslerResizingGroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerResizingGroupBox2, "BaslerResizingGroupBox2")
        Me.BaslerResizingGroupBox2.Name = "BaslerResizingGroupBox2"
        Me.BaslerResizingGroupBox2.TabStop = False
        '
        'uiNegTotal
        '
        Me.uiNegTotal.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiNegTotal, "uiNegTotal")
        Me.uiNegTotal.DeviceData = Nothing
        Me.uiNegTotal.DeviceFormat = Nothing
        Me.uiNegTotal.DeviceNumIncrement = Nothing
        Me.uiNegTotal.DeviceNumMax = Nothing
        Me.uiNegTotal.DeviceNumMin = Nothing
        Me.uiNegTotal.DeviceNumZeroAllowed = False
        Me.uiNegTotal.IgnoreDeviceAndSettingsRead = False
        Me.uiNegTotal.IsValidObject = False
        Me.uiNegTotal.Name = "uiNegTotal"
        Me.uiNegTotal.SpecialAltDisplayUnit = Nothing
        Me.uiNegTotal.SpecialDisplayUnit = Nothing
        Me.uiNegTotal.TextBoxReadOnly = False
        Me.uiNegTotal.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNegTotal.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiNegTotal.Unit = Nothing
        Me.uiNegTotal.UseSpecialDisplayUnit = False
        '
        'uiNegPhaseB
        '
        Me.uiNegPhaseB.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiNegPhaseB, "uiNegPhaseB")
        Me.uiNegPhaseB.DeviceData = Nothing
        Me.uiNegPhaseB.DeviceFormat = Nothing
        Me.uiNegPhaseB.DeviceNumIncrement = Nothing
        Me.uiNegPhaseB.DeviceNumMax = Nothing
        Me.uiNegPhaseB.DeviceNumMin = Nothing
        Me.uiNegPhaseB.DeviceNumZeroAllowed = False
        Me.uiNegPhaseB.IgnoreDeviceAndSettingsRead = False
        Me.uiNegPhaseB.IsValidObject = False
        Me.uiNegPhaseB.Name = "uiNegPhaseB"
        Me.uiNegPhaseB.SpecialAltDisplayUnit = Nothing
        Me.uiNegPhaseB.SpecialDisplayUnit = Nothing
        Me.uiNegPhaseB.TextBoxReadOnly = False
        Me.uiNegPhaseB.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNegPhaseB.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiNegPhaseB.Unit = Nothing
        Me.uiNegPhaseB.UseSpecialDisplayUnit = False
        '
        'uiNegPhaseC
        '
        Me.uiNegPhaseC.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiNegPhaseC, "uiNegPhaseC")
        Me.uiNegPhaseC.DeviceData = Nothing
        Me.uiNegPhaseC.DeviceFormat = Nothing
        Me.uiNegPhaseC.DeviceNumIncrement = Nothing
        Me.uiNegPhaseC.DeviceNumMax = Nothing
        Me.uiNegPhaseC.DeviceNumMin = Nothing
        Me.uiNegPhaseC.DeviceNumZeroAllowed = False
        Me.uiNegPhaseC.IgnoreDeviceAndSettingsRead = False
        Me.uiNegPhaseC.IsValidObject = False
        Me.uiNegPhaseC.Name = "uiNegPhaseC"
        Me.uiNegPhaseC.SpecialAltDisplayUnit = Nothing
        Me.uiNegPhaseC.SpecialDisplayUnit = Nothing
        Me.uiNegPhaseC.TextBoxReadOnly = False
        Me.uiNegPhaseC.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNegPhaseC.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiNegPhaseC.Unit = Nothing
        Me.uiNegPhaseC.UseSpecialDisplayUnit = False
        '
        'uiNegPhaseA
        '
        Me.uiNegPhaseA.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiNegPhaseA, "uiNegPhaseA")
        Me.uiNegPhaseA.DeviceData = Nothing
        Me.uiNegPhaseA.DeviceFormat = Nothing
        Me.uiNegPhaseA.DeviceNumIncrement = Nothing
        Me.uiNegPhaseA.DeviceNumMax = Nothing
        Me.uiNegPhaseA.DeviceNumMin = Nothing
        Me.uiNegPhaseA.DeviceNumZeroAllowed = False
        Me.uiNegPhaseA.IgnoreDeviceAndSettingsRead = False
        Me.uiNegPhaseA.IsValidObject = False
        Me.uiNegPhaseA.Name = "uiNegPhaseA"
        Me.uiNegPhaseA.SpecialAltDisplayUnit = Nothing
        Me.uiNegPhaseA.SpecialDisplayUnit = Nothing
        Me.uiNegPhaseA.TextBoxReadOnly = False
        Me.uiNegPhaseA.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiNegPhaseA.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiNegPhaseA.Unit = Nothing
        Me.uiNegPhaseA.UseSpecialDisplayUnit = False
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.BaslerResizingGroupBox1)
        Me.FlowLayoutPanel1.Controls.Add(Me.BaslerResizingGroupBox2)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'DemandWattEditor
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "DemandWattEditor"
        Me.TabText = "DemandCurrentEditor"
        Me.Controls.SetChildIndex(Me.FlowLayoutPanel1, 0)
        Me.BaslerResizingGroupBox1.ResumeLayout(False)
        Me.BaslerResizingGroupBox2.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BaslerResizingGroupBox1 As CustomControls.BaslerGroupBox
    Friend WithEvents uiPhaseC As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPhaseB As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTotal As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiPhaseA As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents BaslerResizingGroupBox2 As CustomControls.BaslerGroupBox
    Friend WithEvents uiNegTotal As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiNegPhaseB As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiNegPhaseC As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiNegPhaseA As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel

End Class
