<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DemandCurrentEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DemandCurrentEditor))
        Me.uiCurrentGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiCurrentIC = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiCurrentIB = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiCurrentIG = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiCurrentIA = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSequenceCurrentGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSeqCurrent3I0 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSeqCurrentI2 = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiCurrentGroup.SuspendLayout()
        Me.uiSequenceCurrentGroup.SuspendLayout()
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
        'uiCurrentGroup
        '
        Me.uiCurrentGroup.Controls.Add(Me.uiCurrentIC)
        Me.uiCurrentGroup.Controls.Add(Me.uiCurrentIB)
        Me.uiCurrentGroup.Controls.Add(Me.uiCurrentIG)
        Me.uiCurrentGroup.Controls.Add(Me.uiCurrentIA)
        Me.uiCurrentGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiCurrentGroup, "uiCurrentGroup")
        Me.uiCurrentGroup.Name = "uiCurrentGroup"
        Me.uiCurrentGroup.TabStop = False
        '
        'uiCurrentIC
        '
        Me.uiCurrentIC.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiCurrentIC, "uiCurrentIC")
        Me.uiCurrentIC.DeviceData = Nothing
        Me.uiCurrentIC.DeviceFormat = Nothing
        Me.uiCurrentIC.DeviceNumIncrement = Nothing
        Me.uiCurrentIC.DeviceNumMax = Nothing
        Me.uiCurrentIC.DeviceNumMin = Nothing
        Me.uiCurrentIC.DeviceNumZeroAllowed = False
        Me.uiCurrentIC.IgnoreDeviceAndSettingsRead = False
        Me.uiCurrentIC.IsValidObject = False
        Me.uiCurrentIC.Name = "uiCurrentIC"
        Me.uiCurrentIC.SpecialAltDisplayUnit = Nothing
        Me.uiCurrentIC.SpecialDisplayUnit = Nothing
        Me.uiCurrentIC.TextBoxReadOnly = False
        Me.uiCurrentIC.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiCurrentIC.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiCurrentIC.Unit = Nothing
        Me.uiCurrentIC.UseSpecialDisplayUnit = False
        '
        'uiCurrentIB
        '
        Me.uiCurrentIB.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiCurrentIB, "uiCurrentIB")
        Me.uiCurrentIB.DeviceData = Nothing
        Me.uiCurrentIB.DeviceFormat = Nothing
        Me.uiCurrentIB.DeviceNumIncrement = Nothing
        Me.uiCurrentIB.DeviceNumMax = Nothing
        Me.uiCurrentIB.DeviceNumMin = Nothing
        Me.uiCurrentIB.DeviceNumZeroAllowed = False
        Me.uiCurrentIB.IgnoreDeviceAndSettingsRead = False
        Me.uiCurrentIB.IsValidObject = False
        Me.uiCurrentIB.Name = "uiCurrentIB"
        Me.uiCurrentIB.SpecialAltDisplayUnit = Nothing
        Me.uiCurrentIB.SpecialDisplayUnit = Nothing
        Me.uiCurrentIB.TextBoxReadOnly = False
        Me.uiCurrentIB.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiCurrentIB.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiCurrentIB.Unit = Nothing
        Me.uiCurrentIB.UseSpecialDisplayUnit = False
        '
        'uiCurrentIG
        '
        Me.uiCurrentIG.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiCurrentIG, "uiCurrentIG")
        Me.uiCurrentIG.DeviceData = Nothing
        Me.uiCurrentIG.DeviceFormat = Nothing
        Me.uiCurrentIG.DeviceNumIncrement = Nothing
        Me.uiCurrentIG.DeviceNumMax = Nothing
        Me.uiCurrentIG.DeviceNumMin = Nothing
        Me.uiCurrentIG.DeviceNumZeroAllowed = False
        Me.uiCurrentIG.IgnoreDeviceAndSettingsRead = False
        Me.uiCurrentIG.IsValidObject = False
        Me.uiCurrentIG.Name = "uiCurrentIG"
        Me.uiCurrentIG.SpecialAltDisplayUnit = Nothing
        Me.uiCurrentIG.SpecialDisplayUnit = Nothing
        Me.uiCurrentIG.TextBoxReadOnly = False
        Me.uiCurrentIG.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiCurrentIG.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiCurrentIG.Unit = Nothing
        Me.uiCurrentIG.UseSpecialDisplayUnit = False
        '
        'uiCurrentIA
        '
        Me.uiCurrentIA.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiCurrentIA, "uiCurrentIA")
        Me.uiCurrentIA.DeviceData = Nothing
        Me.uiCurrentIA.DeviceFormat = Nothing
        Me.uiCurrentIA.DeviceNumIncrement = Nothing
        Me.uiCurrentIA.DeviceNumMax = Nothing
        Me.uiCurrentIA.DeviceNumMin = Nothing
        Me.uiCurrentIA.DeviceNumZeroAllowed = False
        Me.uiCurrentIA.IgnoreDeviceAndSettingsRead = False
        Me.uiCurrentIA.IsValidObject = False
        Me.uiCurrentIA.Name = "uiCurrentIA"
        Me.uiCurrentIA.SpecialAltDisplayUnit = Nothing
        Me.uiCurrentIA.SpecialDisplayUnit = Nothing
        Me.uiCurrentIA.TextBoxReadOnly = False
        Me.uiCurrentIA.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiCurrentIA.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiCurrentIA.Unit = Nothing
        Me.uiCurrentIA.UseSpecialDisplayUnit = False
        '
        'uiSequenceCurrentGroup
        '
        Me.uiSequenceCurrentGroup.Controls.Add(Me.uiSeqCurrent3I0)
        Me.uiSequenceCurrentGroup.Controls.Add(Me.uiSeqCurrentI2)
        Me.uiSequenceCurrentGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiSequenceCurrentGroup, "uiSequenceCurrentGroup")
        Me.uiSequenceCurrentGroup.Name = "uiSequenceCurrentGroup"
        Me.uiSequenceCurrentGroup.TabStop = False
        '
        'uiSeqCurrent3I0
        '
        Me.uiSeqCurrent3I0.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiSeqCurrent3I0, "uiSeqCurrent3I0")
        Me.uiSeqCurrent3I0.DeviceData = Nothing
        Me.uiSeqCurrent3I0.DeviceFormat = Nothing
        Me.uiSeqCurrent3I0.DeviceNumIncrement = Nothing
        Me.uiSeqCurrent3I0.DeviceNumMax = Nothing
        Me.uiSeqCurrent3I0.DeviceNumMin = Nothing
        Me.uiSeqCurrent3I0.DeviceNumZeroAllowed = False
        Me.uiSeqCurrent3I0.IgnoreDeviceAndSettingsRead = False
        Me.uiSeqCurrent3I0.IsValidObject = False
        Me.uiSeqCurrent3I0.Name = "uiSeqCurrent3I0"
        Me.uiSeqCurrent3I0.SpecialAltDisplayUnit = Nothing
        Me.uiSeqCurrent3I0.SpecialDisplayUnit = Nothing
        Me.uiSeqCurrent3I0.TextBoxReadOnly = False
        Me.uiSeqCurrent3I0.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSeqCurrent3I0.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiSeqCurrent3I0.Unit = Nothing
        Me.uiSeqCurrent3I0.UseSpecialDisplayUnit = False
        '
        'uiSeqCurrentI2
        '
        Me.uiSeqCurrentI2.AllowUpDownArrows = True
        resources.ApplyResources(Me.uiSeqCurrentI2, "uiSeqCurrentI2")
        Me.uiSeqCurrentI2.DeviceData = Nothing
        Me.uiSeqCurrentI2.DeviceFormat = Nothing
        Me.uiSeqCurrentI2.DeviceNumIncrement = Nothing
        Me.uiSeqCurrentI2.DeviceNumMax = Nothing
        Me.uiSeqCurrentI2.DeviceNumMin = Nothing
        Me.uiSeqCurrentI2.DeviceNumZeroAllowed = False
        Me.uiSeqCurrentI2.IgnoreDeviceAndSettingsRead = False
        Me.uiSeqCurrentI2.IsValidObject = False
        Me.uiSeqCurrentI2.Name = "uiSeqCurrentI2"
        Me.uiSeqCurrentI2.SpecialAltDisplayUnit = Nothing
        Me.uiSeqCurrentI2.SpecialDisplayUnit = Nothing
        Me.uiSeqCurrentI2.TextBoxReadOnly = False
        Me.uiSeqCurrentI2.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSeqCurrentI2.TextBoxSize = New System.Drawing.Size(250, 20)
        Me.uiSeqCurrentI2.Unit = Nothing
        Me.uiSeqCurrentI2.UseSpecialDisplayUnit = False
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.uiCurrentGroup)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiSequenceCurrentGroup)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'DemandCurrentEditor
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "DemandCurrentEditor"
        Me.TabText = "DemandCurrentEditor"
        Me.Controls.SetChildIndex(Me.FlowLayoutPanel1, 0)
        Me.uiCurrentGroup.ResumeLayout(False)
        Me.uiSequenceCurrentGroup.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiCurrentGroup As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiCurrentIC As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiCurrentIB As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiCurrentIG As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiCurrentIA As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiSequenceCurrentGroup As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiSeqCurrent3I0 As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiSeqCurrentI2 As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel

End Class
